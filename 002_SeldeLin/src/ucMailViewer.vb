' Displays one e-mail inside a Windows Forms user control: the body goes either to a WebBrowser as
' HTML or to the text control txtMessage as plain text, and an attachment goes either to the
' embedded viewer UcViewerNeu1 or to the program the shell associates with it. DisplayData stores
' the body strings that DisplayMessage and GetText/GetHtmlText read later. The MailImageID array
' holds GdPicture image handles filled by SetImageID; PrintData and SaveViewerData merge them into
' a temporary multipage TIFF, and ClearMailImageRAM frees them. The Emailgeladen and
' BearbeiteGamma events are raised here and also passed on from UcViewerNeu1.
Imports MimeKit
Imports GdPicture12
Public Class ucMailViewer
    Inherits System.Windows.Forms.UserControl
    Public Document As Dokument
    Public Email As MimeMessage
    Private _MailText As String
    Private _MailHtmlText As String
    Private PrintAfterComplete As Boolean

    Public Event Emailgeladen(ByVal sender As Object, ByVal e As Boolean)
    Public Event BearbeiteGamma(ByVal sender As Object, ByVal e As Boolean)
    ''' <summary>
    ''' Declared with upper bound 250, so it has 251 slots. A value of zero marks an empty slot. The
    ''' print, save and clear loops only walk indices 0 to 199.
    ''' </summary>
    Private MailImageID(250) As Integer
    Private MailImageIDTemp As Integer

    ''' <summary>
    ''' Logger obtained from NLog for this class.
    ''' </summary>
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Public Function GetText() As String
        Return _MailText
    End Function

    Public Function GetHtmlText() As String
        Return _MailHtmlText
    End Function

    Public Sub SetImageID(ByVal Index As Integer, ByVal Wert As Integer)
        MailImageID(Index) = Wert
    End Sub

    Public Function getImageID() As Integer()
        Return MailImageID
    End Function

    ''' <summary>
    ''' Fires whenever a child control is removed from this control, and each time it frees the
    ''' stored GdPicture images.
    ''' </summary>
    Private Sub ucMailViewer_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlRemoved
        ClearMailImageRAM()
    End Sub

    Public Sub New()

        ' Aufruf für den Designer erforderlich.
        Dim glMgr As New LicenseManager
        ' The keys are registered before InitializeComponent creates the child controls.
        glMgr.RegisterKEY("YOUR_GDPICTURE_LICENSE_KEY_1")
        glMgr.RegisterKEY("YOUR_GDPICTURE_LICENSE_KEY_2")
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub ucMailViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three display controls fill the whole area and start hidden, and DisplayData or
        ' ZeigeAnhang later decides which one becomes visible.
        If ArchivIsLoading = False Then
            UcViewerNeu1.NurWerkzeugExportundSonstigesAnzeigen()
            UcViewerNeu1.Dock = DockStyle.Fill
            UcViewerNeu1.Visible = False
            txtMessage.Dock = DockStyle.Fill
            txtMessage.Visible = False
            WebBrowser.Dock = DockStyle.Fill
            WebBrowser.Visible = False
        End If
    End Sub

    Private Sub txtMessage_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.MouseEnter
        ' Focus is only taken on hover when none of the three mail forms is loaded, so typing in
        ' those forms is not interrupted.
        If IsFormLoaded("frmeMailRead") = True Or IsFormLoaded("frmeMailSend") = True Or IsFormLoaded("frmeMailSuche") = True Then Exit Sub
        txtMessage.Focus()
    End Sub


    Private Sub ucViewer_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsFormLoaded("frmeMailRead") = True Or IsFormLoaded("frmeMailSend") = True Or IsFormLoaded("frmeMailSuche") = True Then Exit Sub
        ucViewer.Focus()
    End Sub

    Public Sub wb_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsFormLoaded("frmeMailRead") = True Or IsFormLoaded("frmeMailSend") = True Or IsFormLoaded("frmeMailSuche") = True Then Exit Sub
        WebBrowser.Document.Focus()
    End Sub

    ''' <summary>
    ''' HTML wins over plain text. For example, MailHtmlText "&lt;p&gt;Hi&lt;/p&gt;" with MailText
    ''' "Hi" shows only the WebBrowser and leaves _MailText empty.
    ''' </summary>
    Public Sub DisplayData(Optional ByVal MailText As String = "", Optional ByVal MailHtmlText As String = "", Optional ByVal AnzeigeRaster As Integer = 1)

        ' All display controls are hidden first, so exactly one becomes visible in each branch
        ' below.
        UcViewerNeu1.Visible = False
        ucViewer.Visible = False
        txtMessage.Visible = False
        WebBrowser.Visible = False

        _MailHtmlText = ""
        _MailText = ""

        If MailHtmlText <> "" Then
            _MailHtmlText = MailHtmlText
            WebBrowser.Visible = True
            WebBrowser.DocumentText = MailHtmlText
            RaiseEvent Emailgeladen(Me, True)
            Exit Sub
        ElseIf MailText <> "" Then
            _MailText = MailText
            txtMessage.Visible = True
            txtMessage.Load(MailText, NorvoZo.StringStreamType.PlainText)
            RaiseEvent Emailgeladen(Me, True)
            Exit Sub
        ElseIf MailHtmlText = "" And MailText = "" Then
            ' With no content at all, a placeholder text is shown and stored in _MailText, and
            ' Emailgeladen is not raised.
            _MailText = "Diese Nachricht enthält keinen Inhalt..."
            txtMessage.Visible = True
            txtMessage.Load(_MailText, NorvoZo.StringStreamType.PlainText)
            Exit Sub
        Else
            UcViewerNeu1.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Shows the body again from the strings DisplayData stored. An empty HTML string falls back to
    ''' the text control, which also covers the placeholder case.
    ''' </summary>
    Public Sub DisplayMessage()
        ucViewer.Visible = False
        UcViewerNeu1.Visible = False
        txtMessage.Visible = False
        WebBrowser.Visible = False

        If _MailHtmlText <> "" Then
            WebBrowser.Visible = True
        Else
            txtMessage.Visible = True
        End If
        RaiseEvent Emailgeladen(Me, True)
    End Sub


    Public Sub PrintData(Optional ByVal Druckername As String = "")

        ' The output is chosen by which control is visible, checked in order: text control, image
        ' viewer, then the browser.
        If txtMessage.Visible = True Then

            If Druckername = "" Then
                txtMessage.Print("SeldeLin - Druckvorgang")
            Else
                Dim pd As New System.Drawing.Printing.PrintDocument
                pd.DocumentName = "SeldeLin - Druckvorgang"

                pd.PrinterSettings.FromPage = 1
                ' Page range runs from 1 to the text control's current page count.
                pd.PrinterSettings.ToPage = txtMessage.GetPages.Count

                txtMessage.Print(pd)
            End If
            Exit Sub
        Else
            If ucViewer.Visible = True Then

                ' Slot 0 must hold an image, otherwise the user is asked to open a document first.
                If MailImageID(0) = 0 Then
                    MsgBox("Bitte öffnen Sie zuerst ein Dokument oder Bild...")
                    Exit Sub
                End If

                MailImageIDTemp = 0
                ' The first non-empty slot creates the multipage TIFF and each later one is
                ' inserted with page position i + 1.
                For i As Integer = 0 To 199
                    If MailImageID(i) <> 0 Then
                        If MailImageIDTemp = 0 Then
                            MailImageIDTemp = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(MailImageID(i))
                        Else
                            oGdPictureImaging.TiffInsertPageFromGdPictureImage(MailImageIDTemp, i + 1, MailImageID(i))
                        End If
                    End If
                Next

                oGdPictureImaging.PrintSetDocumentName("SeldeLin - Druckvorgang")
                If Druckername = "" Then
                    oGdPictureImaging.PrintDialogFit(MailImageIDTemp, Me)
                Else
                    oGdPictureImaging.PrintSetActivePrinter(Druckername)
                    oGdPictureImaging.PrintFit(MailImageIDTemp)
                End If

                ' The merged TIFF exists only for this print job and is released right after it.
                oGdPictureImaging.ReleaseGdPictureImage(MailImageIDTemp)
            Else
                If Druckername = "" Then
                    WebBrowser.ShowPrintDialog()
                Else
                    WebBrowser.Print()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same merge as PrintData and writes the result as a PDF to Filename. It does nothing
    ''' when slot 0 is empty.
    ''' </summary>
    Public Sub SaveViewerData(ByVal Filename As String)
        If MailImageID(0) = 0 Then Exit Sub

        MailImageIDTemp = 0
        For i As Integer = 0 To 199
            If MailImageID(i) <> 0 Then
                If MailImageIDTemp = 0 Then
                    MailImageIDTemp = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(MailImageID(i))
                Else
                    oGdPictureImaging.TiffInsertPageFromGdPictureImage(MailImageIDTemp, i + 1, MailImageID(i))
                End If
            End If
        Next
        oGdPictureImaging.SaveAsPDF(MailImageIDTemp, Filename, False, "", "", "", "", "")
        oGdPictureImaging.ReleaseGdPictureImage(MailImageIDTemp)
    End Sub

    ''' <summary>
    ''' Tries the embedded viewer first. If the viewer returns any status other than OK, the
    ''' attachment is written to the temp folder and opened by the shell.
    ''' </summary>
    Public Sub ZeigeAnhang(ByVal MyAttachment As System.IO.MemoryStream, ByVal MyFilename As String)

        Try
            MDIform.Cursor = Cursors.WaitCursor

            If UcViewerNeu1.ZeigeDokumentAn(MyAttachment) = GdPictureStatus.OK Then
                UcViewerNeu1.Visible = True
                txtMessage.Visible = False
                WebBrowser.Visible = False
            Else
                Dim MyStream As System.IO.FileStream

                ' A previous copy is deleted if possible, and failures are ignored because
                ' FileMode.Create overwrites the file anyway.
                If System.IO.File.Exists(Tempverzeichnis & MyFilename) = True Then
                    Try
                        System.IO.File.Delete(Tempverzeichnis & MyFilename)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    MyStream = New System.IO.FileStream(Tempverzeichnis & MyFilename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Catch
                    ' If the original name cannot be used, the file is renamed to "attachment"
                    ' plus its last four characters, so "Rechnung März.pdf" becomes
                    ' "attachment.pdf".
                    MyFilename = "attachment" & Strings.Right(MyFilename, 4)
                    If System.IO.File.Exists(Tempverzeichnis & MyFilename) = True Then
                        Try
                            System.IO.File.Delete(Tempverzeichnis & MyFilename)
                        Catch ex As Exception
                        End Try
                    End If
                    MyStream = New System.IO.FileStream(Tempverzeichnis & MyFilename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                End Try

                ' MemoryStream.WriteTo writes the whole buffer no matter where the stream's
                ' position is.
                MyAttachment.WriteTo(MyStream)
                MyStream.Close()
                Process.Start(Tempverzeichnis & MyFilename)
                ' The cursor is reset on each exit path, including the exception handler.
                MDIform.Cursor = Cursors.Default
                Exit Sub
            End If
            MDIform.Cursor = Cursors.Default

        Catch ex As Exception
            MDIform.Cursor = Cursors.Default
            LogFile(ex, True, "")
        End Try
    End Sub


    Public Sub Clear()
        txtMessage.Clear()
        ' Setting an empty DocumentText navigates to about:blank, which WebBrowser_Navigating lets
        ' through.
        WebBrowser.DocumentText = ""
        txtMessage.Visible = False
        UcViewerNeu1.Visible = False
        WebBrowser.Visible = False
    End Sub

    ''' <summary>
    ''' Handlers are attached again after each load because every new document brings new elements.
    ''' </summary>
    Private Sub WebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser.DocumentCompleted
        WebBrowser.Document.AttachEventHandler("onmouseover", AddressOf wb_MouseEnter)
        Dim links = WebBrowser.Document.Links
        For Each link As HtmlElement In links
            link.AttachEventHandler("onclick", AddressOf LinkClicked)
        Next
    End Sub

    Private Sub LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The href is read from the element that has focus when the click happens.
        Dim link = WebBrowser.Document.ActiveElement.GetAttribute("href")
        If Not link.Contains("mailto:") Then
            Dim target As Uri = Nothing
            ' Only absolute http and https links are handed to the shell. Other schemes and
            ' relative links are ignored, and mailto links are handled in WebBrowser_Navigating.
            If Uri.TryCreate(link, UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                Process.Start(target.AbsoluteUri)
            End If
        End If
    End Sub

    Private Sub ClearMailImageRAM()
        For i As Integer = 0 To 199
            If MailImageID(i) <> 0 Then
                oGdPictureImaging.ReleaseGdPictureImage(MailImageID(i))
                MailImageID(i) = 0
            End If
        Next

        ' MailImageIDTemp is only released here and is not set back to zero.
        If MailImageIDTemp <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(MailImageIDTemp)
    End Sub

    Private Sub WebBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser.Navigating
        Try
            If Strings.Left(LCase(e.Url.ToString), 7) = "mailto:" Then
                Dim frmMailsend As New frmeMailSend

                frmMailsend.Show()
                frmMailsend.cboEmpfänger.Text = Strings.Right(e.Url.ToString, Len(e.Url.ToString) - 7)
                e.Cancel = True
            Else
                ' Any URL that contains both "@" and "." is treated as an address and passed on
                ' whole.
                If InStr(e.Url.ToString, "@") > 0 And InStr(e.Url.ToString, ".") > 0 Then
                    Dim frmMailsend As New frmeMailSend

                    frmMailsend.Show()
                    frmMailsend.cboEmpfänger.Text = e.Url.ToString
                    e.Cancel = True
                Else
                    ' Apart from about:blank, every navigation inside the control is cancelled, so
                    ' links never open in this browser and are only opened externally through
                    ' LinkClicked. Exceptions here are swallowed.
                    If e.Url.ToString <> "about:blank" Then e.Cancel = True
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Passes on the viewer's load event as Emailgeladen, keeping the viewer as sender.
    ''' </summary>
    Public Sub ucMailviewer_DokumentGeladen(ByVal Sender As Object, ByVal e As Boolean) Handles UcViewerNeu1.DokumentGeladen
        RaiseEvent Emailgeladen(Sender, e)
    End Sub

    ''' <summary>
    ''' Passes on the viewer's gamma request without changing it.
    ''' </summary>
    Public Sub ucMailViewer_BearbeiteGamma(ByVal sender As Object, ByVal e As Boolean) Handles UcViewerNeu1.BearbeiteGamma
        RaiseEvent BearbeiteGamma(sender, e)
    End Sub
End Class
