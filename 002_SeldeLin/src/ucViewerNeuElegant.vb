''' <summary>
''' A user control that shows a document in a viewer next to a thumbnail panel and a page-navigation
''' footer. Each ZeigeDokumentAn overload loads the document from a stream, a byte array or an image
''' id. It then fills the thumbnails from the viewer, writes the page count and syncs the
''' current-page box. The previous and next buttons and the page box move the viewer and then resync
''' the box through UpdateToolStripUI. Custom annotations are painted by their model id.
''' </summary>
Public Class ucViewerNeuElegant
    
    ''' <summary>
    ''' Only the integer overload sets this field. The other overloads leave the last stored id, or
    ''' 0, in place.
    ''' </summary>
    Public GdpImageId As Integer = 0
    Private Sub CloseDocument()

        GdViewer1.CloseDocument()
        ThumbnailEx1.ClearAllItems()

    End Sub
    Function ZeigeDokumentAn(ByVal DokumentStream As IO.Stream) As GdPicture12.GdPictureStatus
        Me.Visible = True


        ' The viewer's status is returned unchanged. The thumbnails, page count and page box are
        ' refreshed even when loading fails.
        Dim zuRückgebenderStatus = GdViewer1.DisplayFromStream(DokumentStream)

        ThumbnailEx1.LoadFromGdViewer(GdViewer1)
        LbMaxSeitenAnzahl.Text = GdViewer1.PageCount.ToString
        UpdateToolStripUI()
        Return zuRückgebenderStatus

    End Function
    Function ZeigeDokumentAn(ByVal DokumentArray() As Byte) As GdPicture12.GdPictureStatus
        Me.Visible = True


        Dim zuRückgebenderStatus = GdViewer1.DisplayFromByteArray(DokumentArray)

        ThumbnailEx1.LoadFromGdViewer(GdViewer1)
        LbMaxSeitenAnzahl.Text = GdViewer1.PageCount.ToString
        UpdateToolStripUI()
        Return zuRückgebenderStatus

    End Function
    Function ZeigeDokumentAn(ByVal DokumentGdpImageID As Integer) As GdPicture12.GdPictureStatus
        Me.Visible = True


        Dim zuRückgebenderStatus = GdViewer1.DisplayFromGdPictureImage(DokumentGdpImageID)

        ThumbnailEx1.LoadFromGdViewer(GdViewer1)
        LbMaxSeitenAnzahl.Text = GdViewer1.PageCount.ToString
        UpdateToolStripUI()
        ' The id is stored only after the display call, whatever status it returned.
        GdpImageId = DokumentGdpImageID
        Return zuRückgebenderStatus

    End Function
    Private Sub UpdateToolStripUI()


        ' CurrentPage is converted implicitly to text.
        TbAktuelleSeite.Text = GdViewer1.CurrentPage


    End Sub
    Private Sub ThumbnailEx1_MouseUp(sender As Object, e As MouseEventArgs)
        UpdateToolStripUI()
    End Sub
    Private Sub TbAktuelleSeite_KeyUp(sender As Object, e As KeyEventArgs) Handles TbAktuelleSeite.KeyUp
        Wait(500)
        Dim sheetIndex As Integer = 0

        ' Non-numeric text is left in the box untouched. A number outside 1..PageCount, such as 0
        ' or PageCount+1, resets the box to the current page. A valid number displays that page
        ' and keeps the typed text.
        If Integer.TryParse(TbAktuelleSeite.Text, sheetIndex) Then

            If sheetIndex > 0 And sheetIndex <= GdViewer1.PageCount Then
                GdViewer1.DisplayPage(sheetIndex)
            Else
                UpdateToolStripUI()
            End If
        End If
    End Sub

    Private Sub BtnKlappe_Click(sender As Object, e As EventArgs) Handles BtnKlappe.Click
        ' The button text doubles as the panel state: ">" means the thumbnail panel is open. Trim
        ' tolerates padded text.
        If Trim(BtnKlappe.Text) = ">" Then
            SplitContainer1.Panel2Collapsed = True
            BtnKlappe.Text = "<"
        Else
            SplitContainer1.Panel2Collapsed = False
            BtnKlappe.Text = ">"
        End If

    End Sub

    Public Sub ClearViewer()
        GdViewer1.Clear()
        ThumbnailEx1.ClearAllItems()
    End Sub


    ''' <summary>
    ''' Nothing here restores these parts. BtnKlappe_Click cannot be used afterwards because the
    ''' button is hidden.
    ''' </summary>
    Public Sub UIausblenden()
        SplitContainer1.Panel2Collapsed = True
        BtnKlappe.Visible = False
        PanelFußleiste.Visible = False
    End Sub

    Private Sub btnCustomAnnotation2_Click(sender As Object, e As System.EventArgs)
        GdViewer1.AddCustomAnnotInteractive(2)
    End Sub


    Private Sub GdViewer1_OnCustomAnnotationPaint(Annot As GdPicture12.Annotations.AnnotationCustom, g As Graphics) Handles GdViewer1.OnCustomAnnotationPaint
        ' Left/Top act as the centre point. With Left=1, Top=1, Width=2, Height=2, model 1 draws a
        ' closed triangle through (0,2), (1,0) and (2,2). Other model ids draw nothing.
        Select Case Annot.ModelID
            Case 1  ' red lines annotation
                Using p As New Drawing2D.GraphicsPath()
                    p.AddLine(New PointF(Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2), New PointF(Annot.Left, Annot.Top - Annot.Height / 2))
                    p.AddLine(New PointF(Annot.Left, Annot.Top - Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2))
                    p.CloseFigure()
                    g.DrawPath(New System.Drawing.Pen(Brushes.Red, 0.1F), p)
                End Using

            Case 2
                ' This draws a red X. X is also red at the editing stage where you move / resize the object.
                Annot.Width = 0.01
                ' The size is forced to 0.01 on every paint, so the X always spans 0.01 around
                ' Left/Top, however the user resized it.
                Annot.Height = 0.01
                ' Don't save current matrix, as we have no rotation. DO NOT USE g.Save() as it will unfortunately save the original Display quality which is BAD.

                g.DrawLine(New System.Drawing.Pen(Brushes.Red, 0.1F), Annot.Left - Annot.Width / 2, Annot.Top - Annot.Height / 2, Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2)
                g.DrawLine(New System.Drawing.Pen(Brushes.Red, 0.1F), Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2, Annot.Left + Annot.Width / 2, Annot.Top - Annot.Height / 2)

        End Select

        ' This runs after every custom annotation paint, whatever the model id.
        If IsFormLoaded("frmImage") Then
            frmImage.tmrAddAnn.Enabled = True
        End If


    End Sub

    Private Sub BtnVorherigeSeite_Click(sender As Object, e As EventArgs) Handles BtnVorherigeSeite.Click
        ' The page box is resynced after the move.
        GdViewer1.DisplayPreviousPage()
        UpdateToolStripUI()
    End Sub

    Private Sub BtnNächsteSeite_Click(sender As Object, e As EventArgs) Handles BtnNächsteSeite.Click
        GdViewer1.DisplayNextPage()
        UpdateToolStripUI()
    End Sub
End Class
